/*
 * Exports database tables, or selected rows together with the rows linked to them by foreign keys,
 * into XML data and schema files on a background thread. Progress is reported to a log and,
 * optionally, to a wait window. Each public Export method starts a new thread that enters RunJob.
 * RunJob holds a lock, so only one job at a time uses the shared table list m_arrTables. The table
 * jobs load whole tables. The row job walks foreign keys from each chosen primary key value
 * through fDown and fUp, gathering rows per table. WriteDataTableToXml then writes every gathered
 * DataTable next to a schema built from that table's stored definition, and all messages pass
 * through RaisedLog.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

using System.Data;
using MSILog;
using ZennoLin;
using DraleDor;
using TFUITools;
using BRADATEC;

namespace TFImportExport2Xml
{
    /// <summary>
    /// Every job on an instance shares the managers, the table list and the visited sets held here.
    /// Jobs therefore must not overlap, and RunJob's lock keeps them serial.
    /// </summary>
    public class clsExport
    {
        /// <summary>
        /// Receives every RaisedLog message, whether or not the wait window is shown.
        /// </summary>
        clsLog m_LogMng;
        /// <summary>
        /// Reset at the start of each row job. Only AddToDataTable advances it, when it appends a
        /// row to a table that already has columns.
        /// </summary>
        int m_iRowCounterExported = 0;
        /// <summary>
        /// Set once in the constructor. Every wait-window helper and the finalizer check it before
        /// touching m_frmReport, which stays null when it is false.
        /// </summary>
        bool m_bShowReportingForm = false;
        frmWaitAndReport m_frmReport;
        /// <summary>
        /// Rebuilt from the job's connection string at the start of every job. GetData is used
        /// throughout to turn a database, table or column id into its name.
        /// </summary>
        clsTFMng m_TFMng;
        clsDatabaseConcept m_TFDB;
        clsTelsaFramWork m_DBMng;

        private delegate void delLog(eLogType e, string strLog);
        private enum eLogType
        {
            Success = 0,
            Error = 1,
            Warnning = 2
        }
        /// <summary>
        /// Within this class, the only handler is the one CreateWaitWindow adds, so with the window
        /// off only m_LogMng receives messages.
        /// </summary>
        private event delLog m_eventLog = null;
        private void RaisedLog(eLogType e, string strLog)
        {
            // The handler is copied to a local before it is tested, so a concurrent unsubscribe
            // cannot turn it null between the check and the call.
            delLog o = m_eventLog;
            if (o != null)
                o(e, strLog);

            // Warnings go to the report log; no other value of eLogType is handled.
            switch(e)
            {
                    case eLogType.Error:
                    m_LogMng.AddErrorLog(strLog, 1, 3);
                    break;

                    case eLogType.Success:
                    m_LogMng.AddSuccessfullyLog(strLog, 1, 3);
                    break;

                    case eLogType.Warnning:
                    m_LogMng.AddReportLog(strLog, 1, 3);
                    break;
            }
        }

        /// <summary>
        /// Holds one entry per table id, as AddTable ensures. RunJob clears it before each job, but
        /// a row job does not clear it between primary key values.
        /// </summary>
        List<clsTable> m_arrTables = new List<clsTable>();
        /// <summary>
        /// Serializes RunJob, because the threads started by overlapping Export calls all share the
        /// fields above.
        /// </summary>
        private readonly object m_oJobLock = new object();
        /// <summary>
        /// Keys have the form "tableId|value", for example "T1|42". fDown and fUp use separate
        /// sets, so a row that fDown has visited can still be walked by fUp.
        /// </summary>
        HashSet<string> m_setVisitedDown = new HashSet<string>();
        HashSet<string> m_setVisitedUp = new HashSet<string>();
        /// <summary>
        /// Pairs a table's id and name with the DataTable that gathers its exported rows, plus the
        /// database it is read from.
        /// </summary>
        class clsTable
        {
            public string m_strDatabaseName = "";
            public string m_strId = "";// id in TF
            public string m_strName = "";// name in db
            /// <summary>
            /// Starts with no columns. AddToDataTable treats a column count of zero as the signal
            /// that the first fill, which also brings the schema, is due.
            /// </summary>
            public DataTable m_dt;

            public clsTable(string strDatabaseName, string strTableId, string strTableName)
            {
                m_strDatabaseName = strDatabaseName;
                m_strId = strTableId;
                m_strName = strTableName;
                m_dt = new DataTable();
                m_dt.TableName = m_strName;
            }
        }

        /// <summary>
        /// The wait form is created and shown on the thread that constructs the object, while every
        /// job later runs on a worker thread.
        /// </summary>
        public clsExport(bool bShowPleaseWaitWindow)
        {
            m_LogMng = new clsLog("Export", false, 0);
            m_bShowReportingForm = bShowPleaseWaitWindow;
            CreateWaitWindow();
        }
        /// <summary>
        /// A finalizer runs on the finalizer thread, so it posts CloseWaitWindow to the form's own
        /// thread with BeginInvoke. The checks skip a form that is already disposed or has no
        /// handle, because BeginInvoke needs a handle.
        /// </summary>
        ~clsExport()
        {
            frmWaitAndReport frm = m_frmReport;
            if (m_bShowReportingForm && frm != null && !frm.IsDisposed && frm.IsHandleCreated)
            {
                try
                {
                    frm.BeginInvoke(new MethodInvoker(CloseWaitWindow));
                }
                catch (InvalidOperationException)
                {
                    // The window was closed in the meantime.
                }
            }
        }

        /// <summary>
        /// Maps each log type to the matching report kind in the form's list. It runs on whichever
        /// thread raised the log, which for jobs is the worker thread.
        /// </summary>
        private void clsExport_m_eventLog(eLogType e, string strLog)
        {
            switch(e)
            {
                case eLogType.Error:
                    m_frmReport.AddItemToListView(frmWaitAndReport.eReport.Error, strLog);
                    break;

                case eLogType.Success:
                    m_frmReport.AddItemToListView(frmWaitAndReport.eReport.Success, strLog);
                    break;

                case eLogType.Warnning:
                    m_frmReport.AddItemToListView(frmWaitAndReport.eReport.Warnning, strLog);
                    break;
            }
        }

        /// <summary>
        /// Returns as soon as the thread starts. The caller gets results only as log messages,
        /// window entries and files. Table names come from the m_strData of each cache row.
        /// </summary>
        public void ExportListOfTables(string strConnectionString, string strDatabaseId, List<clsSharedColumnTelsaFrameWork_CacheRow> listTables, bool bTmpFile = false, string strDirectory = "")
        {
            System.Threading.Thread th = new System.Threading.Thread(() => thJob_ExportListOfTables(strConnectionString, strDatabaseId, listTables, bTmpFile, strDirectory));
            th.Start();
        }
        /// <summary>
        /// Same as the cache-row overload, but each table name is looked up from its id through
        /// m_TFMng.GetData.
        /// </summary>
        public void ExportListOfTables(string strConnectionString, string strDatabaseId, List<string> listTableIds, bool bTmpFile = false, string strDirectory = "")
        {
            System.Threading.Thread th = new System.Threading.Thread(() => thJob_ExportListOfTables(strConnectionString, strDatabaseId, listTableIds, bTmpFile, strDirectory));
            th.Start();
        }
        /// <summary>
        /// Exports the rows of one table whose primary key has one of the given values, along with
        /// the rows reached from them by foreign keys.
        /// </summary>
        public void ExportListOfRows(string strConnectionString, string strTableIdInTF, List<string> listPKValueInTable, bool bTmpFile = false, string strDirectory = "")
        {
            System.Threading.Thread th = new System.Threading.Thread(() => thJob_ExportListOfRows(strConnectionString, strTableIdInTF, listPKValueInTable, bTmpFile, strDirectory));
            th.Start();
        }

        // thJob_ (Thread Jobs):
        private void thJob_ExportListOfTables(string strConnectionString, string strDatabaseId, List<clsSharedColumnTelsaFrameWork_CacheRow> listTables, bool bTmpFile, string strDirectory)
        {
            RunJob("Export Tables", () => Job_ExportListOfTables(strConnectionString, strDatabaseId, listTables, bTmpFile, strDirectory));
        }
        private void thJob_ExportListOfTables(string strConnectionString, string strDatabaseId, List<string> listTableIds, bool bTmpFile, string strDirectory)
        {
            RunJob("Export Tables", () => Job_ExportListOfTables(strConnectionString, strDatabaseId, listTableIds, bTmpFile, strDirectory));
        }
        private void thJob_ExportListOfRows(string strConnectionString, string strTableIdInTF, List<string> listPKValueInTable, bool bTmpFile, string strDirectory)
        {
            RunJob("Export Selected Rows", () => Job_ExportListOfRows(strConnectionString, strTableIdInTF, listPKValueInTable, bTmpFile, strDirectory));
        }
        /// <summary>
        /// Runs one job at a time on an emptied table list. The window is started and finished
        /// around the job so its list shows this run's messages; an error is logged there.
        /// </summary>
        private void RunJob(string strTitle, Action job)
        {
            // Overlapping Export calls wait here. The lock does not fix the order in which their
            // jobs run.
            lock (m_oJobLock)
            {
                // Cleared before the job starts, so a run never writes tables gathered by an
                // earlier job.
                m_arrTables.Clear();
                StartWaitWindow(strTitle);
                try
                {
                    job();
                }
                catch (Exception ex)
                {
                    // Only the message is kept. The job ends at the failing step, so tables
                    // gathered after the last WriteDataTableToXml call are not written.
                    RaisedLog(eLogType.Error, ex.Message);
                }
                finally
                {
                    // Runs even after an exception, so the window always leaves its busy state.
                    StopWaitWindow();
                }
            }
        }

        /// <summary>
        /// Loads each listed table in full into m_arrTables, then writes them all at once.
        /// </summary>
        private void Job_ExportListOfTables(string strConnectionString, string strDatabaseId, List<clsSharedColumnTelsaFrameWork_CacheRow> listTables, bool bTmpFile, string strDirectory)
        {
            m_TFMng = new clsTFMng(strConnectionString);
            m_DBMng = new clsTelsaFramWork(strConnectionString);
            m_TFDB = new clsDatabaseConcept(strConnectionString);
            string strDatabaseName = "";
            string strOutMassge = "";
            // A null strDatabaseId throws here. RunJob catches the exception and logs it, and
            // nothing is exported.
            if (strDatabaseId.Length != 0)
            {// If we Know the DatabaseId
                // With a known id, the database name is resolved once and used for every table in
                // the list.
                strDatabaseName = m_TFMng.GetData(strDatabaseId);
            }
            // Else == 0 : means we don't know DatabaseId, we have to fetch it every time

            for (int t = 0; t < listTables.Count; t++)
            {
                if (strDatabaseId.Length == 0)
                {// If we don't Know the DatabaseId, we have to fetch it every time
                    // Without an id, each table's database is looked up separately, so the list
                    // may span several databases.
                    clsSharedColumnTelsaFrameWork_CacheRow databaseRow = m_TFMng.GetDatabaseOfThisTable(listTables[t].m_strId);
                    strDatabaseName = databaseRow.m_strData;
                }

                // Fill the DataTable from original sql table
                clsTable tmp = new clsTable(strDatabaseName, listTables[t].m_strId, listTables[t].m_strData);
                strOutMassge = "";
                // The table name goes into the query as given, without brackets or a schema.
                clsGeneralTools.FillDataTable(strConnectionString, "select * from " + tmp.m_strName, ref tmp.m_dt, ref strOutMassge, strDatabaseName);
                // A non-empty message means the load failed. The table is logged, left out of
                // m_arrTables and skipped.
                if (!string.IsNullOrEmpty(strOutMassge))
                {
                    RaisedLog(eLogType.Error, tmp.m_strName + " : " + strOutMassge);
                    continue;
                }
                m_arrTables.Add(tmp);

                // The number is the table's position in the input list, not a count of successes.
                // If the second table fails, the third still logs "3 table is found".
                RaisedLog(eLogType.Success, (t + 1).ToString() + " table is found for exporting : " + tmp.m_strName);
            }

            // If every table failed, m_arrTables is empty and no file is written.
            WriteDataTableToXml(bTmpFile, strDirectory);
        }
        private void Job_ExportListOfTables(string strConnectionString, string strDatabaseId, List<string> listTableIds, bool bTmpFile, string strDirectory)
        {
            m_TFMng = new clsTFMng(strConnectionString);
            m_DBMng = new clsTelsaFramWork(strConnectionString);
            m_TFDB = new clsDatabaseConcept(strConnectionString);
            string strDatabaseName = "";
            string strOutMassge = "";
            if (strDatabaseId.Length != 0)
            {// If we Know the DatabaseId
                strDatabaseName = m_TFMng.GetData(strDatabaseId);
            }
            // Else == 0 : means we don't know DatabaseId, we have to fetch it every time

            for (int t = 0; t < listTableIds.Count; t++)
            {
                if (strDatabaseId.Length == 0)
                {// If we don't Know the DatabaseId, we have to fetch it every time
                    clsSharedColumnTelsaFrameWork_CacheRow databaseRow = m_TFMng.GetDatabaseOfThisTable(listTableIds[t]);
                    strDatabaseName = databaseRow.m_strData;
                }

                // Fill the DataTable from original sql table
                clsTable tmp = new clsTable(strDatabaseName, listTableIds[t], m_TFMng.GetData(listTableIds[t]));
                strOutMassge = "";
                // Unlike the cache-row overload, this overload wraps the name in brackets under
                // the dbo schema.
                clsGeneralTools.FillDataTable(strConnectionString, "select * from [dbo].[" + tmp.m_strName + "]", ref tmp.m_dt, ref strOutMassge, strDatabaseName);
                if (!string.IsNullOrEmpty(strOutMassge))
                {
                    RaisedLog(eLogType.Error, tmp.m_strName + " : " + strOutMassge);
                    continue;
                }
                m_arrTables.Add(tmp);

                RaisedLog(eLogType.Success, (t + 1).ToString() + " table is found for exporting : " + tmp.m_strName);
            }

            WriteDataTableToXml(bTmpFile, strDirectory);
        }
        private void Job_ExportListOfRows(string strConnectionString, string strTableIdInTF, List<string> listPKValueInTable, bool bTmpFile, string strDirectory)
        {
            // These resets matter because the same instance may run several jobs, and visited keys
            // from a previous job would otherwise suppress rows.
            m_iRowCounterExported = 0;
            m_setVisitedDown.Clear();
            m_setVisitedUp.Clear();
            m_TFMng = new clsTFMng(strConnectionString);
            m_DBMng = new clsTelsaFramWork(strConnectionString);
            m_TFDB = new clsDatabaseConcept(strConnectionString);

            // The database found for the starting table is also used for every related table the
            // walk reaches.
            clsSharedColumnTelsaFrameWork_CacheRow databaseRow = m_TFMng.GetDatabaseOfThisTable(strTableIdInTF);
            string strDatabaseId = databaseRow.m_strId;
            string strDatabaseName = databaseRow.m_strData;

            // m_strId is the PK column's id, used in lookups and relations; m_strData is its name,
            // used to read values from rows.
            clsSharedColumnTelsaFrameWork_CacheRow pkColumnRow = m_TFMng.GetIdOfPKColumnOfTable(strTableIdInTF);
            string strPKColumnId = pkColumnRow.m_strId;
            string strPKColumnName = pkColumnRow.m_strData;

            for (int iPkRow = 0; iPkRow < listPKValueInTable.Count; iPkRow++)
            {
                string strPKValue = listPKValueInTable[iPkRow];

                fDown(strConnectionString, strDatabaseName, strTableIdInTF, strPKColumnId, strPKColumnName, strPKValue);
                fUp(strConnectionString, strDatabaseName, strTableIdInTF, strPKColumnId, strPKColumnName, strPKValue);

                // This runs after each value, and m_arrTables keeps growing across values. With
                // three values, each file is rewritten up to three times, and the last write holds
                // the rows of all three.
                WriteDataTableToXml(bTmpFile, strDirectory);
            }
        }

        /*Down the column.*/
        private void fDown(string strConnectionString, string strDatabaseName, string strTableId, string strPKColumnId, string strPKColumnName, string strValue)
        {
            // Add returns false for a key already present. This stops revisits and endless loops
            // through cyclic references.
            if (!m_setVisitedDown.Add(strTableId + "|" + strValue))
                return;
            clsTable tmp;
            // AddTable runs before the row check, so a table whose row is missing still stays in
            // m_arrTables and is still written.
            tmp = AddTable(strDatabaseName, strTableId);

            DataTable dt1 = new DataTable();
            FillDataTable(ref dt1, strConnectionString, strDatabaseName, tmp.m_strId, tmp.m_strName, strPKColumnId, strValue);
            // No match, or more than one match on the key value, stops the walk at this row.
            if (dt1.Rows.Count != 1)
                return;

            AddToDataTable(ref tmp.m_dt, strConnectionString, strDatabaseName, tmp.m_strId, tmp.m_strName, strPKColumnId, strPKColumnName, strValue);

            // Lists the foreign key columns, in any table, that refer to this primary key column.
            List<clsSharedColumnTelsaFrameWork_CacheRow> listAllFKRelatedToThisColumn = m_TFMng.GetAllFKFromThisColumn(strPKColumnId);
            for (int i_in_fkCol = 0; i_in_fkCol < listAllFKRelatedToThisColumn.Count; i_in_fkCol++)
            {
                // Finds the table that owns the foreign key column, then its name through GetData.
                string strTableOfFK = m_TFMng.GetTableIdOfThisColumn(listAllFKRelatedToThisColumn[i_in_fkCol].m_strId).m_strId;// Get the Table related to this FK
                string strTableOfFK_DataBaseName = m_TFMng.GetData(strTableOfFK);

                DataTable dt2 = new DataTable();
                // Loads the rows of that table whose foreign key holds this value, meaning the
                // rows that point at the current row.
                FillDataTable(ref dt2, strConnectionString, strDatabaseName, strTableOfFK, strTableOfFK_DataBaseName, listAllFKRelatedToThisColumn[i_in_fkCol].m_strId, strValue);

                clsSharedColumnTelsaFrameWork_CacheRow pkColumnOfFKTable = m_TFMng.GetIdOfPKColumnOfTable(strTableOfFK);
                for (int i_inDataTable_withThisPKValue = 0; i_inDataTable_withThisPKValue < dt2.Rows.Count; i_inDataTable_withThisPKValue++)
                {
                    // Each referring row is walked down to its own dependents and up through its
                    // own references, using that table's key.
                    fDown(strConnectionString, strDatabaseName, strTableOfFK, pkColumnOfFKTable.m_strId, pkColumnOfFKTable.m_strData, dt2.Rows[i_inDataTable_withThisPKValue][pkColumnOfFKTable.m_strData].ToString());
                    fUp(strConnectionString, strDatabaseName, strTableOfFK, pkColumnOfFKTable.m_strId, pkColumnOfFKTable.m_strData, dt2.Rows[i_inDataTable_withThisPKValue][pkColumnOfFKTable.m_strData].ToString());
                }
            }
        }// fDown.
        /*Up the column */
        private void fUp(string strConnectionString, string strDatabaseName, string strTableId, string strPKColumnId, string strPKColumnName, string strValue)
        {
            if (!m_setVisitedUp.Add(strTableId + "|" + strValue))
                return;
            clsTable tmp;
            tmp=AddTable(strDatabaseName, strTableId);

            DataTable dt1=new DataTable();
            FillDataTable(ref dt1, strConnectionString, strDatabaseName, tmp.m_strId, tmp.m_strName, strPKColumnId, strValue);
            if (dt1.Rows.Count != 1)
                return;

            AddToDataTable(ref tmp.m_dt, strConnectionString, strDatabaseName, tmp.m_strId, tmp.m_strName, strPKColumnId, strPKColumnName, strValue);

            List<clsSharedColumnTelsaFrameWork_CacheRow> arrAllFKRelatedToThisColumnInThisTable = m_TFMng.GetAllFKFromThisColumnInThisTable(tmp.m_strId, strPKColumnId);
            for (int i_in_fkCol = 0; i_in_fkCol < arrAllFKRelatedToThisColumnInThisTable.Count; i_in_fkCol++)
            {
                DataTable dt2 = new DataTable();
                // Looks up the row of this same table whose primary key equals the value stored in
                // the related column of the current row.
                FillDataTable(ref dt2, strConnectionString, strDatabaseName, tmp.m_strId, tmp.m_strName, strPKColumnId, dt1.Rows[0][arrAllFKRelatedToThisColumnInThisTable[i_in_fkCol].m_strData].ToString());

                for (int i_inDataTable_withThisPKValue = 0; i_inDataTable_withThisPKValue < dt2.Rows.Count; i_inDataTable_withThisPKValue++)
                {
                    // Recurses within the same table until a value repeats or no single matching
                    // row is found.
                    fUp(strConnectionString, strDatabaseName, strTableId, strPKColumnId, strPKColumnName, dt2.Rows[i_inDataTable_withThisPKValue][strPKColumnName].ToString());
                }
            }
        }// fUp.

        /// <summary>
        /// Linear search by id, so each table id gets at most one entry. The name is fetched from
        /// m_TFMng only when the entry is first created.
        /// </summary>
        private clsTable AddTable(string strDatabaseName, string strTableId)
        {
            for(int t=0;t<m_arrTables.Count;t++)
            {
                if(m_arrTables[t].m_strId==strTableId)
                {
                    return m_arrTables[t];
                }
            }

            m_arrTables.Add(new clsTable(strDatabaseName, strTableId, m_TFMng.GetData(strTableId)));
            return m_arrTables[m_arrTables.Count-1];
        }
        /// <summary>
        /// The first call fills an empty DataTable from the query, which also sets its columns.
        /// Later calls append a row only if no row with that key value is present yet.
        /// </summary>
        private void AddToDataTable(ref DataTable dtOut, string strConnectionString, string strDatabaseName, string strTableId, string strTableName, string strColumnId, string strPKName, string strValue)
        {
            if (dtOut.Columns.Count == 0)
            {// If DataTable has no column

                FillDataTable(ref dtOut, strConnectionString, strDatabaseName, strTableId, strTableName, strColumnId, strValue);
            }
            else
            {
                // For key column Id and value O'Neil, the filter becomes "Id = 'O''Neil'", because
                // a single quote is doubled inside the literal.
                string strSearch = string.Format("{0} = '{1}'", strPKName, (strValue ?? "").Replace("'", "''"));
                DataRow[] foundRows = dtOut.Select(strSearch);

                if (foundRows.Count() < 1)
                {
                    FillDataTable(ref dtOut, strConnectionString, strDatabaseName, strTableId, strTableName, strColumnId, strValue);
                    // This is a post-increment, so the first appended row logs "0 row is found".
                    // The first fill of an empty table logs nothing.
                    RaisedLog(eLogType.Success, (m_iRowCounterExported++).ToString() + " row is found for exporting.");
                }
            }
        }
        /// <summary>
        /// The query's error message is not checked here. Callers see a failed or empty query only
        /// as a DataTable with no matching rows.
        /// </summary>
        private void FillDataTable(ref DataTable dt, string strConnectionString, string strDatabaseName, string strTableId, string strTableName, string strColumnId, string strValue)
        {
            string strOutMassge = "";
            string strColumnName = m_TFMng.GetData(strColumnId);
            // The column name is resolved from its id. A null value is compared as an empty
            // string, and quotes are doubled as in AddToDataTable.
            clsGeneralTools.FillDataTable(strConnectionString, "select * from " + strTableName + " where " + strColumnName + "='" + (strValue ?? "").Replace("'", "''") + "'", ref dt,ref strOutMassge, strDatabaseName);
            // Resets the name after the fill, so the DataTable keeps the table's name whatever the
            // fill set.
            dt.TableName = strTableName;
        }
        /// <summary>
        /// For each gathered table, it writes a schema file and then a data file. bTmp is passed on
        /// to every path builder.
        /// </summary>
        private void WriteDataTableToXml(bool bTmp, string strDirectory)
        {
            for (int t = 0; t < m_arrTables.Count; t++)
            {
                // The table's definition is read by its id from the TelsaFrameWork database and
                // used to build the schema.
                BRADATEC.clsTable oTable = m_TFDB.ReadTable("TelsaFrameWork", m_arrTables[t].m_strId);

                // An empty directory selects the default paths, built from the database name and
                // the table name. Otherwise the paths come from the given directory and the table
                // name alone.
                if (strDirectory.Length == 0)
                {
                    clsXml.SetSchema(clsXml.GetTelsaXmlSchmaFilePath(m_arrTables[t].m_strDatabaseName, m_arrTables[t].m_strName, bTmp), ref oTable);
                    clsXml.LoadFromDataTableToXml(clsXml.GetTelsaXmlFilePath(m_arrTables[t].m_strDatabaseName, m_arrTables[t].m_strName, bTmp), m_arrTables[t].m_dt);
                }
                else
                {
                    clsXml.SetSchema(clsXml.GetXmlSchmaFilePath(strDirectory, m_arrTables[t].m_strName, bTmp), ref oTable);
                    clsXml.LoadFromDataTableToXml(clsXml.GetXmlFilePath(strDirectory, m_arrTables[t].m_strName, bTmp), m_arrTables[t].m_dt);
                }
            }
        }

        /// <summary>
        /// With the window on, the form's list handler is subscribed and the form is shown.
        /// Otherwise the form and the subscription are never created.
        /// </summary>
        private void CreateWaitWindow()
        {
            if (m_bShowReportingForm)
            {
                m_frmReport = new frmWaitAndReport();
                this.m_eventLog += new delLog(clsExport_m_eventLog);
                m_frmReport.Show();
            }
        }
        /// <summary>
        /// Called by the finalizer through BeginInvoke, so it runs on the form's thread.
        /// </summary>
        private void CloseWaitWindow()
        {
            if (m_bShowReportingForm)
            {
            m_frmReport.Close();
            }
        }
        /// <summary>
        /// Puts the form into its busy state under the given title at the start of each job.
        /// </summary>
        private void StartWaitWindow(string strReport)
        {
            if (m_bShowReportingForm)
            {
            m_frmReport.Start(strReport);
            }
        }
        /// <summary>
        /// Ends the busy state. RunJob calls it from a finally block.
        /// </summary>
        private void StopWaitWindow()
        {
            if (m_bShowReportingForm)
            {
            m_frmReport.Finish();
            }
        }

        /// <summary>
        /// Pairs a table id with the primary key value of one row in that table.
        /// </summary>
        class clsInputPairs
        {
            public string m_strTableIdInTF = "";
            public string m_strRowPKId = "";
        }
    }
}
