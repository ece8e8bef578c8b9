/*
 * Imports table data from XML files into SQL Server tables, with each job running on its own
 * background thread. For each table, clsTable loads the XML rows and the current SQL rows. When
 * the SQL table is empty, the XML rows are written through a command-builder adapter. Otherwise
 * rows are matched by key value and split into new and changed rows, which are written with
 * generated insert and update statements. Foreign-key disable scripts run for every listed table
 * before any import, and the enable scripts run after all imports. Messages go to clsLog and, when
 * the wait window is on, to frmWaitAndReport through m_eventLog.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using System.Threading;
using TFUITools;
using MSILog;
using BRADATEC;

namespace TFImportExport2Xml
{
    public class clsImport
    {
        private delegate void delLog(eLogType e, string strLog);
        private enum eLogType { Success, Error, Warnning, }
        /// <summary>
        /// Only CreateWaitWindow subscribes to this event, and only when the report form is shown.
        /// Otherwise it stays null, which is why RaisedLog checks it.
        /// </summary>
        private event delLog m_eventLog;
        /// <summary>
        /// Sends a message to the window handler, if one is subscribed, and then to m_LogMng.
        /// Warnning messages are written as report entries rather than as a separate warning kind.
        /// </summary>
        private void RaisedLog(eLogType e, string strLog)
        {
            if (m_eventLog != null)
            {
                m_eventLog(e, strLog);
            }
            switch (e)
            {
                case eLogType.Error:
                    m_LogMng.AddErrorLog(strLog);
                    break;
                case eLogType.Success:
                    m_LogMng.AddSuccessfullyLog(strLog);
                    break;
                case eLogType.Warnning:
                    m_LogMng.AddReportLog(strLog);
                    break;
            }
        }
        /// <summary>
        /// Created once in the constructor and shared by every job this instance starts.
        /// </summary>
        clsLog m_LogMng;

        /// <summary>
        /// Holds the working tables for one imported table. m_dtXml receives the file's rows and
        /// m_dtSql the full current SQL contents. The insert and update tables start empty, with
        /// the SQL table's columns, and are filled only by CompareXmlWithSql.
        /// </summary>
        private class clsTable
        {
            public string m_strTableName;
            public string m_strPKColumnName;
            System.Data.SqlClient.SqlDataAdapter m_aXml;
            DataTable m_dtXml = new DataTable();
            DataTable m_dtSql = new DataTable();
            DataTable m_dtInsert = new DataTable();
            DataTable m_dtUpdateBefore = new DataTable();
            DataTable m_dtUpdateNew = new DataTable();
            public clsTable(string strConnectionString, string strXmlSchmaFileName)
            {
                // The data file path is the schema path with every "Schema" removed. For example,
                // "D:\x\OrdersSchema.xml" becomes "D:\x\Orders.xml", which gives the table name
                // "Orders".
                string strXmlFile = strXmlSchmaFileName.Replace("Schema", "");
                m_strTableName = System.IO.Path.GetFileNameWithoutExtension(strXmlFile);
                // The column read from the schema file is the key used to match XML rows with SQL
                // rows, both here and in the update statements.
                m_strPKColumnName = clsXml.GetFKColumnNameFromSchemaFile(strXmlSchmaFileName);
                string strEx = "";

                try{
                    // The "is null" filter on the key column is meant to return the table's
                    // columns with no rows. This gives m_dtXml the SQL schema before the XML is
                    // read into it. The adapter is kept for InsertInSqlAllTheDataTable.
                    m_aXml = new System.Data.SqlClient.SqlDataAdapter("select * from [dbo]." + QuoteName(m_strTableName) + " where " + QuoteName(m_strPKColumnName) + " is null", strConnectionString);
                    m_aXml.Fill(m_dtXml);
                }catch{  }
                

                // An error from the full-table fill aborts construction with an exception, which
                // the job loops catch and log.
                clsGeneralTools.FillDataTable(strConnectionString, "select * from [dbo]." + QuoteName(m_strTableName), ref m_dtSql,ref strEx);
                if (!string.IsNullOrEmpty(strEx))
                {
                    throw new Exception(strEx);
                }
                // These three fills use the same key-is-null query, so they only supply empty
                // tables with the right columns as containers for ImportRow.
                clsGeneralTools.FillDataTable(strConnectionString, "select * from [dbo]." + QuoteName(m_strTableName) + " where " + QuoteName(m_strPKColumnName) + " is null", ref m_dtUpdateBefore,ref strEx);
                clsGeneralTools.FillDataTable(strConnectionString, "select * from [dbo]." + QuoteName(m_strTableName) + " where " + QuoteName(m_strPKColumnName) + " is null", ref m_dtUpdateNew, ref strEx);
                clsGeneralTools.FillDataTable(strConnectionString, "select * from [dbo]." + QuoteName(m_strTableName) + " where " + QuoteName(m_strPKColumnName) + " is null", ref m_dtInsert, ref strEx);

                m_dtXml .TableName = m_strTableName;
                m_dtSql.TableName = m_strTableName;
                m_dtUpdateBefore.TableName = m_strTableName;
                m_dtUpdateNew.TableName = m_strTableName;
                m_dtInsert.TableName = m_strTableName;

                // The XML is read last, after m_dtXml already has the SQL table's column layout.
                ReadXmlToDataTable(ref m_dtXml, strXmlFile);
            }
            private void ReadXmlToDataTable(ref DataTable dt, string strXmlFile)
            {
                clsXml.LoadFromXmlToDataTabel(strXmlFile, ref dt);
            }
            /// <summary>
            /// Used only when the SQL table has no rows. Update sends m_dtXml's pending row changes
            /// through the commands the builder generates from the adapter's select. Any exception
            /// is turned into the strLog text instead of being thrown.
            /// </summary>
            public void InsertInSqlAllTheDataTable(ref string strLog)
            {
                try
                {
                    // The builder is never read, but constructing it attaches it to m_aXml, and
                    // that is how Update obtains its generated insert command.
                    System.Data.SqlClient.SqlCommandBuilder cmdBldr = new System.Data.SqlClient.SqlCommandBuilder(m_aXml);
                    m_aXml.Update(m_dtXml);
                    strLog = "DataTable Count for importing : " + m_dtXml.Rows.Count + ", Imported successfully.";
                }
                catch (Exception ec)
                {
                    strLog = "ex in Import : " + ec.Message;
                }
            }
            /// <summary>
            /// For each XML row, looks up the SQL row with the same key. A missing row is copied to
            /// m_dtInsert. A found row is copied, old and new, into the update pair only if some
            /// column differs.
            /// </summary>
            public void CompareXmlWithSql()
            {
                for (int iRowSql = 0; iRowSql < m_dtXml.Rows.Count; iRowSql++)
                {
                    DataRow drFind = IsInSql(m_dtXml.Rows[iRowSql][m_strPKColumnName].ToString());
                    if (drFind == null)
                    {
                        m_dtInsert.ImportRow(m_dtXml.Rows[iRowSql]);
                    }
                    else
                    {
                        bool bNeedToUpdate = false;
                        // Columns are compared by position over m_dtSql's column count, so m_dtXml
                        // must have the SQL table's columns in the same order.
                        for (int iCol = 0; iCol < m_dtSql.Columns.Count; iCol++)
                        {
                            if (m_dtXml.Rows[iRowSql][iCol] == DBNull.Value)
                            {
                                // A null in the XML counts as a change only when the SQL value is
                                // not null.
                                if (drFind[iCol] != DBNull.Value)
                                {
                                    bNeedToUpdate = true;
                                    break;
                                }
                            }
                            else
                            {
                                // Compared as lowercase strings, so "Abc" and "abc" are equal.
                                // Because DBNull.ToString() is "", an empty XML string also equals
                                // a SQL null.
                                if (m_dtXml.Rows[iRowSql][iCol].ToString().ToLower() != drFind[iCol].ToString().ToLower())
                                {
                                    bNeedToUpdate = true;
                                    break;
                                }
                            }
                        }
                        if (bNeedToUpdate)
                        {
                            // Both versions are kept side by side so frmUpdateInImport can show
                            // the old and new values of each changed row.
                            m_dtUpdateBefore.ImportRow(drFind);
                            m_dtUpdateNew.ImportRow(m_dtXml.Rows[iRowSql]);
                        }
                    }
                }
            }
            /// <summary>
            /// Finds the SQL row by key with a DataTable.Select filter, doubling apostrophes. For
            /// example, the key O'Brien gives "Id = 'O''Brien'". Null is returned unless exactly
            /// one row matches, so a key that appears twice in SQL makes the XML row count as new.
            /// </summary>
            private DataRow IsInSql(string strPKValue)
            {
                string strFilter = string.Format("{0} = '{1}'",m_strPKColumnName, strPKValue.Replace("'", "''"));
                DataRow[] arrDr = m_dtSql.Select(strFilter);
                if (arrDr.Count() == 1)
                {
                    return arrDr[0];
                }
                else
                {
                    return null;
                }
            }
            /// <summary>
            /// These getters return the internal tables themselves, so the caller sees and can
            /// change the same objects.
            /// </summary>
            public DataTable GetInsertList()
            {
                return m_dtInsert;
            }
            public DataTable GetUpdateBeforList()
            {
                return m_dtUpdateBefore;
            }
            public DataTable GetUpdateNewList()
            {
                return m_dtUpdateNew;
            }
            public DataTable GetSql()
            {
                return m_dtSql;
            }
        }
        /// <summary>
        /// Gates every wait-window call. When it is false, m_frmReport stays null.
        /// </summary>
        bool m_bShowReportingForm;
        frmWaitAndReport m_frmReport;
        /// <summary>
        /// The report form is created and shown on the thread that constructs this object, not on
        /// the job threads started later.
        /// </summary>
        public clsImport(bool bShowPleaseWaitWindow)
        {
            m_LogMng = new clsLog("Import", false, 0);
            m_LogMng.AddReportLog("New Object of Import Class is created");
            m_bShowReportingForm = bShowPleaseWaitWindow;
            CreateWaitWindow();
        }
        /// <summary>
        /// The finalizer closes the window when the importer is collected.
        /// </summary>
        ~clsImport()
        {
            frmWaitAndReport frm = m_frmReport;
            if (m_bShowReportingForm && frm != null && !frm.IsDisposed && frm.IsHandleCreated)
            {
                try
                {
                    // The finalizer runs on the finalizer thread, so the close is posted to the
                    // form's own thread with BeginInvoke.
                    frm.BeginInvoke(new MethodInvoker(CloseWaitWindow));
                }
                catch (InvalidOperationException)
                {
                    // The window was closed in the meantime.
                }
            }
        }

        /// <summary>
        /// Maps each log type to a report list entry kind. It is only subscribed when m_frmReport
        /// exists.
        /// </summary>
        void clsImport_m_eventLog(eLogType e, string strLog)
        {
            switch (e)
            {
                case eLogType.Error:
                    m_frmReport.AddItemToListView(frmWaitAndReport.eReport.ePR_Err, strLog);
                    break;
                case eLogType.Success:
                    m_frmReport.AddItemToListView(frmWaitAndReport.eReport.ePR_Scu, strLog);
                    break;
                case eLogType.Warnning:
                    m_frmReport.AddItemToListView(frmWaitAndReport.eReport.ePR_Warn, strLog);
                    break;
            }
        }

        /// <summary>
        /// Starts the job on a new thread and returns immediately. The caller gets no result, and
        /// progress shows only through the logs and the wait window.
        /// </summary>
        public void ImportListOfTable(string strConnectionString, string strDatabaseName, List<string> listTableName, bool bShowUpdateDialog,bool bTmpFile = false, bool bUpdateTable = false)
        {
            System.Threading.Thread thJob = new Thread(() => thJob_ImportListOfTable(strConnectionString, strDatabaseName, listTableName, bShowUpdateDialog,bTmpFile, bUpdateTable));
            thJob.Start();
        }
        /// <summary>
        /// Like ImportListOfTable, but runs over file paths instead of table names.
        /// </summary>
        public void ImportListOfFile(string strConnectionString, string[] strFiles, bool bShowUpdateDialog, bool bTmpFile = false, bool bUpdateTable = false)
        {
            m_LogMng.AddReportLog("Start function");
            System.Threading.Thread thJob = new Thread(() => thJob_ImportListOfFile(strConnectionString, strFiles, bShowUpdateDialog,bTmpFile, bUpdateTable ));
            thJob.Start();
        }

        /// <summary>
        /// Brackets the job between starting and finishing the wait window.
        /// </summary>
        private void thJob_ImportListOfTable(string strConnectionString, string strDatabaseName, List<string> listTableName, bool bShowUpdateDialog, bool bTmpFile, bool bUpdateTable)
        {
            StartWaitWindow("Import Tables");
            Job_ImportListOfTable(strConnectionString, strDatabaseName, listTableName, bShowUpdateDialog,bTmpFile, bUpdateTable);
            StopWaitWindow();
        }
        private void thJob_ImportListOfFile(string strConnectionString, string[] strFiles, bool bShowUpdateDialog,bool bTmpFile, bool bUpdateTable)
        {
            StartWaitWindow("Import Files");
            Job_ImportListOfFile(strConnectionString, strFiles, bShowUpdateDialog, bTmpFile,bUpdateTable);
            StopWaitWindow();
        }
        /// <summary>
        /// Runs in three passes over the same list: disable foreign keys for every table, import
        /// each table, then enable foreign keys for every table. A failed disable or enable is
        /// logged and the loop goes on.
        /// </summary>
        private void Job_ImportListOfTable(string strConnectionString, string strDatabaseName, List<string> listTableName, bool bShowUpdateDialog,bool bTmpFile, bool bUpdateTable)
        {
            m_LogMng.AddReportLog("Cont of array of TableName : " + listTableName.Count);
            string strEx = "";
            for (int i = 0; i < listTableName.Count; i++)
            {
                string strDisableAllFK = clsGenerateScript.GenerateAlterTableDisableAllFKScript(listTableName[i]);
                if (clsGeneralTools.ExecuteCommand(strConnectionString, strDisableAllFK, ref strEx))
                {
                    m_LogMng.AddSuccessfullyLog("Disable all FK of " + listTableName[i]);
                }
                else
                {
                    m_LogMng.AddExceptionLog("Disable all FK of " + listTableName[i] + ". ex: " + strEx);
                }
            }
            for (int i = 0; i < listTableName.Count; i++)
            {
                // Each table is wrapped in its own try, so one failing table does not stop the
                // rest or skip re-enabling the foreign keys.
                try
                {
                    // The schema file path is built by clsXml from the database name, the table
                    // name and bTmpFile.
                    string strSchemaFile = clsXml.GetTelsaXmlSchmaFilePath(strDatabaseName, listTableName[i], bTmpFile);
                    Import(strConnectionString, strSchemaFile, bShowUpdateDialog,bUpdateTable );
                    RaisedLog(eLogType.Success, (i + 1) + " table is imported : " + listTableName[i]);
                }
                catch (Exception ex)
                {
                    m_LogMng.AddExceptionLog(ex.Message);
                }
            }
            for (int i = 0; i < listTableName.Count; i++)
            {
                string strEnableAllFK = clsGenerateScript.GenerateAlterTableEnableAllFKScript(listTableName[i]);
                if (clsGeneralTools.ExecuteCommand(strConnectionString, strEnableAllFK, ref strEx))
                {
                    m_LogMng.AddSuccessfullyLog("Enable all FK of " + listTableName[i]);
                }
                else
                {
                    m_LogMng.AddExceptionLog("Enable all FK of " + listTableName[i] + ". ex: " + strEx);
                }
            }
        }
        /// <summary>
        /// strFiles mixes data files and schema files, told apart by whether the path contains
        /// "Schema". For ["Orders.xml", "OrdersSchema.xml"], the foreign-key scripts run for
        /// "Orders" and the import reads "OrdersSchema.xml".
        /// </summary>
        private void Job_ImportListOfFile(string strConnectionString, string[] strFiles, bool bShowUpdateDialog, bool bTmpFile,bool bUpdateTable)
        {
            m_LogMng.AddReportLog("Start Import list of file.");
            string strEx = "";
            for (int i = 0; i < strFiles.Count(); i++)
            {
                if (!strFiles[i].Contains("Schema"))
                {
                    string strTableName = System.IO.Path.GetFileNameWithoutExtension(strFiles[i]);
                    string strDisableAllFK = clsGenerateScript.GenerateAlterTableDisableAllFKScript(strTableName);
                    if (clsGeneralTools.ExecuteCommand(strConnectionString, strDisableAllFK, ref strEx))
                    {
                        m_LogMng.AddSuccessfullyLog("Disable all FK of " + strTableName);
                    }
                    else
                    {
                        m_LogMng.AddExceptionLog("Disable all FK of " + strTableName + ". ex: " + strEx);
                    }
                }
            }
            for(int i = 0; i < strFiles.Count(); i++)
            {
                try
                {
                    if (strFiles[i].Contains("Schema"))
                    {
                        // This logs the length of the whole array, data files included, once for
                        // each schema file.
                        m_LogMng.AddReportLog("File Count for Import : " + strFiles.Count());
                        Import(strConnectionString, strFiles[i], bShowUpdateDialog,bUpdateTable);
                        // The ordinal counts every file in the array. A schema file at index 3 is
                        // reported as the 4th, even when it is only the second schema file.
                        RaisedLog(eLogType.Success, (i + 1) + "th file is imported : " + strFiles[i]);
                    }
                }
                catch (Exception ex)
                {
                    m_LogMng.AddExceptionLog(ex.Message);
                }
            }
            for (int i = 0; i < strFiles.Count(); i++)
            {
                if (!strFiles[i].Contains("Schema"))
                {
                    string strTableName = System.IO.Path.GetFileNameWithoutExtension(strFiles[i]);
                    string strEnableAllFK = clsGenerateScript.GenerateAlterTableEnableAllFKScript(strTableName);
                    if (clsGeneralTools.ExecuteCommand(strConnectionString, strEnableAllFK, ref strEx))
                    {
                        m_LogMng.AddSuccessfullyLog("Enable all FK of " + strTableName);
                    }
                    else
                    {
                        m_LogMng.AddExceptionLog("Enable all FK of " + strTableName + ". ex: " + strEx);
                    }
                }
            }
        }

        /// <summary>
        /// Imports one table. Building clsTable can throw, and the caller's loop catches it. An
        /// empty SQL table takes the bulk adapter path. Otherwise new rows are always inserted,
        /// while changed rows are updated only after confirmation in the dialog or, without the
        /// dialog, when bUpdateTable is true.
        /// </summary>
        private void Import(string strConnectionString, string strFilePath, bool bShowUpdateDialog, bool bUpdateTable)
        {
            clsTable aImport = new clsTable(strConnectionString, strFilePath);

            DataTable dtSql = aImport.GetSql();
            if (dtSql.Rows.Count == 0)
            {
                m_LogMng.AddReportLog("Table in the sql is empty, So Import all data of xml into table");
                string strLog = "";
                aImport.InsertInSqlAllTheDataTable(ref strLog);
                m_LogMng.AddReportLog(strLog);
            }
            else
            {
                m_LogMng.AddReportLog("Table in the sql is not empty, So it must be compared between xml and table");
                aImport.CompareXmlWithSql();
                DataTable dtInsert = aImport.GetInsertList();
                m_LogMng.AddReportLog("Number of rows to insert : " + dtInsert.Rows.Count);
                DataTable dtUpdateBefor = aImport.GetUpdateBeforList();
                DataTable dtUpdateNew = aImport.GetUpdateNewList();
                m_LogMng.AddReportLog("Number of rows to update : " + dtUpdateNew.Rows.Count);
                
                // Inserts run before the update decision, so they are kept even when the update is
                // declined.
                if (InsertInToSql(strConnectionString, dtInsert, aImport.m_strTableName))
                {
                    m_LogMng.AddReportLog("Insert into table " + aImport.m_strTableName);
                }
                else
                {
                    m_LogMng.AddErrorLog("Insert into table " + aImport.m_strTableName);
                }
                // bIsOk stays false when there are no changed rows, so no update runs.
                bool bIsOk = false;
                if (dtUpdateNew.Rows.Count > 0)
                {
                    if (bShowUpdateDialog)
                    {
                        frmUpdateInImport aFrm = new frmUpdateInImport(dtUpdateBefor, dtUpdateNew);
                        if (aFrm.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                        {
                            bIsOk = true;
                        }
                        else
                        {
                            bIsOk = false;
                        }
                    }
                    else
                    {
                        bIsOk = bUpdateTable;
                    }
                }

                if (bIsOk)
                {
                    // Passing null as the selection updates every changed row.
                    if (UpdateInSql(strConnectionString, dtUpdateNew, aImport.m_strTableName, aImport.m_strPKColumnName, null))
                    {
                        m_LogMng.AddReportLog("Update table " + aImport.m_strTableName);
                    }
                    else
                    {
                        m_LogMng.AddErrorLog("Update table " + aImport.m_strTableName);
                    }
                }
            }
        }
        /// <summary>
        /// Builds and runs one UPDATE per selected row, setting every column, the key included, and
        /// matching the key as a quoted string. For example, Id=5 and Name "A" give: update
        /// [Orders] set [Id] = 5, [Name] = 'A' where [Id]='5'. A failed statement makes the result
        /// false but later rows still run. An exception stops the loop and returns false.
        /// </summary>
        private bool UpdateInSql(string strConnectionString, DataTable dt, string strTableName, string strPKColumnName, List<bool> listSelected)
        {
            bool bIsOk = true;
            try
            {
                string strEx = "";
                System.Text.StringBuilder sbldCommandSql = new System.Text.StringBuilder();
                
                for (int iRow = 0; iRow < dt.Rows.Count; iRow++)
                {
                    // A null listSelected selects all rows. Otherwise it is indexed by row, so it
                    // needs an entry for each row in dt.
                    if (listSelected == null || listSelected[iRow] == true)
                    {
                        sbldCommandSql.Clear();
                        string strSelection = "";
                        for (int iCol = 0; iCol < dt.Columns.Count; iCol++)
                        {
                            strSelection += strSelection.Length == 0 ? "" : ", ";
                            strSelection += QuoteName(dt.Columns[iCol].ColumnName) + " = " + GetValue(dt, iRow, iCol) + "";
                        }
                        sbldCommandSql.AppendFormat("update {0} set {1} where {2}='{3}'", QuoteName(strTableName), strSelection, QuoteName(strPKColumnName),
                                            dt.Rows[iRow][strPKColumnName].ToString().Replace("'", "''"));
                        bIsOk &= clsGeneralTools.ExecuteCommand(strConnectionString, sbldCommandSql.ToString(), ref strEx);
                    }
                }
            }
            catch
            {
                bIsOk = false;
            }
            return bIsOk;
        }
        /// <summary>
        /// Builds and runs one INSERT per row, listing every column. For example: insert into
        /// [Orders] ([Id], [Name]) values (5, 'A'). An empty dt runs nothing and returns true. A
        /// failed statement makes the result false while later rows still run.
        /// </summary>
        private bool InsertInToSql(string strConnectionString, DataTable dt, string strTableName)
        {
            bool bIsOk = true;
            
            try
            {
                string strEx = "";
                System.Text.StringBuilder sbldCommandSql = new System.Text.StringBuilder();

                for (int iRow = 0; iRow < dt.Rows.Count; iRow++)
                {
                    sbldCommandSql.Clear();
                    string strColumn = "";
                    string strValue = "";
                    for (int iCol = 0; iCol < dt.Columns.Count; iCol++)
                    {
                        strColumn += strColumn.Length == 0 ? "" : ", ";
                        strValue += strValue.Length == 0 ? "" : ", ";
                        strColumn += QuoteName(dt.Columns[iCol].ColumnName);
                        strValue += GetValue(dt, iRow, iCol);
                    }
                    sbldCommandSql.AppendFormat("insert into {0} ({1}) values ({2})", QuoteName(strTableName), strColumn, strValue);
                    bIsOk &= clsGeneralTools.ExecuteCommand(strConnectionString, sbldCommandSql.ToString(), ref strEx);
                }
            }
            catch
            {
                bIsOk = false;
            }
            return bIsOk;
        }
        /// <summary>
        /// Renders one cell as a T-SQL literal: NULL, an unquoted number, 1 or 0 for a bool, a
        /// quoted ISO date-time, or a quoted string.
        /// </summary>
        private string GetValue(DataTable dt, int iRow, int iCol)
        {
            if (dt.Rows[iRow][iCol] == DBNull.Value)
            {
                return "NULL";
            }
            else
            {
                if (ColTypeIsNumeric(dt.Columns[iCol]))
                {
                    // The invariant culture is used, so a decimal is always written with a dot
                    // separator, for example 1.5.
                    return Convert.ToString(dt.Rows[iRow][iCol], System.Globalization.CultureInfo.InvariantCulture);
                }
                else if(ColTypeIsBoolean(dt.Columns[iCol]))
                {
                    // Convert.ToInt16(true) is 1, so true is written as 1 and false as 0.
                    return Convert.ToInt16(dt.Rows[iRow][iCol]).ToString();
                }
                else
                {
                    if (dt.Rows[iRow][iCol] is DateTime)
                    {
                        // The ISO form with a "T" separator is read by SQL Server the same way
                        // whatever the session's language or date-format settings are.
                        return "'" + ((DateTime)dt.Rows[iRow][iCol]).ToString("yyyy-MM-ddTHH:mm:ss.fff", System.Globalization.CultureInfo.InvariantCulture) + "'";
                    }
                    // Apostrophes are doubled, so O'Brien becomes 'O''Brien'.
                    return "'" + dt.Rows[iRow][iCol].ToString().Replace("'", "''") + "'";
                }
            }
        }
        /// <summary>
        /// Only these seven types are written unquoted. Other numeric types, such as UInt32 or
        /// SByte, fall through to the quoted-string branch.
        /// </summary>
        private bool ColTypeIsNumeric(DataColumn col)
        {
            if (col.DataType == typeof(Single) || col.DataType == typeof(Double) || col.DataType == typeof(Decimal)
                || col.DataType == typeof(Byte) || col.DataType == typeof(Int16) || col.DataType == typeof(Int32)
                || col.DataType == typeof(Int64))
            {
                return true;
            }
            else
            {
                return false;
            }
        }
        /// <summary>
        /// Wraps a name in brackets and doubles any closing bracket, so "a]b" becomes "[a]]b]". It
        /// is static so the nested clsTable can call it without an instance.
        /// </summary>
        private static string QuoteName(string strName)
        {
            return "[" + strName.Replace("]", "]]") + "]";
        }
        private bool ColTypeIsBoolean(DataColumn col)
        {
            if (col.DataType == typeof(Boolean))
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Called only from the constructor. It subscribes the form handler before showing the
        /// form, so later log messages reach it.
        /// </summary>
        private void CreateWaitWindow()
        {
            if (m_bShowReportingForm)
            {
                m_frmReport = new frmWaitAndReport();
                m_eventLog += new delLog(clsImport_m_eventLog);
                m_frmReport.Show();
            }
        }
        /// <summary>
        /// Reached only through the BeginInvoke posted by the finalizer.
        /// </summary>
        private void CloseWaitWindow()
        {
            if (m_bShowReportingForm)
            {
                m_frmReport.Close();
            }
        }
        private void StartWaitWindow(string strReport)
        {
            if (m_bShowReportingForm)
            {
                m_frmReport.Start(strReport);
            }
        }
        private void StopWaitWindow()
        {
            if (m_bShowReportingForm)
            {
                m_frmReport.Finish();
            }
        }
    }
}
