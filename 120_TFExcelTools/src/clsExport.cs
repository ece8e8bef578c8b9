/*
 * Exports data to CSV files: the result of an SQL query, a whole table, a framework table with
 * chosen columns, a DataTable or a DataGridView. Each public export method stores its log in the
 * static m_LogMng, then starts a new Thread that runs a thJob_ method. That thread starts the wait
 * window's report, writes the file, and then finishes the report. When the constructor is asked to
 * show the wait window, it creates a frmWaitAndReport and subscribes a handler, so every error
 * passed to RaisedLog appears in that window. For framework tables, ExportTFTable reads column
 * metadata through MainClass lookups, lets the user pick columns in frmSetting, and builds a
 * select whose inner joins replace foreign-key values with their display columns.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using PELRAVELLog;
using BRADATEC;
using DraleDor;
using ZennoLin;
using TFUITools;

namespace TFExcelTools
{
    public class clsExport
    {
        #region Class Atributes
        /// <summary>
        /// Signature of the log event: handlers receive the log type and the message text.
        /// </summary>
        private delegate void delLog(eLogType e, string strLog);
        /// <summary>
        /// Static, so it is shared by every instance; each public export method overwrites it with
        /// its log argument, which may be null, and the exception logging below is skipped while it
        /// is null.
        /// </summary>
        public static clsLog m_LogMng;
        enum eLogType
        {
            Success,
            Error,
            Warnning,
        }
        /// <summary>
        /// Raised only through RaisedLog; it has a handler only after CreateWaitWindow has
        /// subscribed ClsExport_m_eventLog.
        /// </summary>
        private event delLog m_eventLog;
        #endregion
        /// <summary>
        /// Set once in the constructor; every wait-window helper checks it before touching
        /// m_frmReport, which is created only when this is true.
        /// </summary>
        bool m_bShowReportingForm;
        frmWaitAndReport m_frmReport;
        // --------------------------------------------------------------------------------
        /// <summary>
        /// Private sub procedure which raise event log
        /// </summary>
        /// <param name="e">
        /// Type of Log
        /// </param>
        /// <param name="strLog">
        /// Log Report
        /// </param>
        /// <returns></returns>
        private void RaisedLog(eLogType e, string strLog)
        {
            switch (e)
            {
                case eLogType.Error:
                    break;
                case eLogType.Success:
                    break;
                case eLogType.Warnning:
                    break;
            };

            // With the wait window off nothing has subscribed, so the null check leaves the log
            // message unreported here.
            if (m_eventLog != null) m_eventLog(e, strLog);
        }
        // --------------------------------------------------------------------------------
        /// <summary>
        /// Private sub procedure which catch the log event and show log in the waiting form
        /// </summary>
        /// <param name="e">Type of log</param>
        /// <param name="strLog">Log string</param>
        /// <returns></returns>
        void ClsExport_m_eventLog(eLogType e, string strLog)
        {
            // Maps the log type onto the window's report categories; Success is shown as
            // Information.
            switch (e)
            {
                case eLogType.Error:
                    m_frmReport.AddItemToListView(frmWaitAndReport.eReport.Error, strLog);
                    break;
                case eLogType.Success:
                    m_frmReport.AddItemToListView(frmWaitAndReport.eReport.Information, strLog);
                    break;
                case eLogType.Warnning:
                    m_frmReport.AddItemToListView(frmWaitAndReport.eReport.Warnning, strLog);
                    break;
            }
        }
        // --------------------------------------------------------------------------------
        /// <summary>
        /// Private sub procedure which make the waiting form.
        /// </summary>
        /// <returns></returns>
        private void CreateWaitWindow()
        {
            if (m_bShowReportingForm)
            {
                m_frmReport = new frmWaitAndReport();
                // Subscribes only together with creating the form, so the handler never runs
                // without an m_frmReport to write to.
                m_eventLog += new delLog(ClsExport_m_eventLog);
                // Shown right away, so the window is already visible before any export method is
                // called.
                m_frmReport.Show();
            }
        }
        // --------------------------------------------------------------------------------
        /// <summary>
        /// Private sub procedure which close the wait form
        /// </summary>
        /// <returns></returns>
        private void CloseWaitWindow()
        {
            if (m_bShowReportingForm)
            {
                m_frmReport.Close();
            }
        }
        // --------------------------------------------------------------------------------
        /// <summary>
        /// Private sub procedure wich start the wait form
        /// </summary>
        /// <param name="strReport">Type of report</param>
        /// <returns></returns>
        private void StartWaitWindow(string strReport)
        {
            if (m_bShowReportingForm)
            {
                m_frmReport.Start(strReport);
            }
        }
        // --------------------------------------------------------------------------------
        /// <summary>
        /// Private sub procedure to finish the report which is shown in the wait form
        /// </summary>
        /// <returns></returns>
        private void StopWaitWindow()
        {
            if (m_bShowReportingForm)
            {
                m_frmReport.Finish();
            }
        }
        // --------------------------------------------------------------------------------
        /// <summary>
        /// Public constructor of the client.
        /// </summary>
        /// <param name="bShowPleaseWaitWindow">
        /// Please wait window visualization.
        /// </param>
        /// <returns></returns>
        public clsExport(bool bShowPleaseWaitWindow)
        {
            m_bShowReportingForm = bShowPleaseWaitWindow;
            // The wait window exists from construction, so the Hide and Show calls in
            // ExportTFTable and the Start and Finish calls in the thread jobs have a form to act
            // on.
            CreateWaitWindow();
        }
        // --------------------------------------------------------------------------------
        /// <summary>
        /// Public destructor of the client.
        /// </summary>
        /// <returns></returns>
        ~clsExport()
        {
            // Copies the field to a local before testing it. BeginInvoke needs a created handle,
            // so the form must exist, be undisposed and have a handle. CloseWaitWindow is queued
            // onto the form's own UI thread because a finalizer runs on the finalizer thread.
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
        // --------------------------------------------------------------------------------
        /// <summary>
        /// Private sub procedure to release null object of the excel COM
        /// </summary>
        /// <param name="obj">Input object to release</param>
        /// <returns></returns>
        private void releaseObject(object obj)
        {
            // Releases a COM runtime callable wrapper with Marshal.ReleaseComObject; a failure is
            // logged to m_LogMng when set, and GC.Collect runs in either case.
            try
            {
                System.Runtime.InteropServices.Marshal.ReleaseComObject(obj);
                obj = null;
            }
            catch (Exception ex)
            {
                if (m_LogMng != null) m_LogMng.AddExceptionLog(ex.Message, 1, 3);

                obj = null;
            }
            finally
            {
                GC.Collect();
            }
        }
        // --------------------------------------------------------------------------------
        /// <summary>
        /// Private function to check that column must be shown in the report or not
        /// </summary>
        /// <param name="strConnectionString">Connection string</param>
        /// <param name="strColId">Col Id</param>
        /// <returns>
        /// true   : not to hide
        /// false  : to hide
        /// </returns>
        private bool IsColumnShow(string strConnectionString, string strColId)
        {
            // Sends one GetHasRight command for the column id. The column is shown (true) unless a
            // returned row's id, lower-cased, equals the fixed id; for example, an empty result
            // gives true.
            MainClass m = new MainClass(strConnectionString);
            Collection<sNorvivexFrameWorkInputs> lstTransferData = new Collection<sNorvivexFrameWorkInputs>();
            lstTransferData.Add(new sNorvivexFrameWorkInputs(eCommandType.GetHasRight, strColId, ""));
            List<clsSharedColumnNorvivexFrameWork_CacheRow> lstReturnData = m.MainFunc(lstTransferData, null);
            clsSharedColumnNorvivexFrameWork_CacheRow r = lstReturnData.FirstOrDefault(d => d.m_strId.ToLower() == "b3c6cc3b-fb57-4999-a06d-d1bb3454857e");
            if (r == null)
                return true;
            return false;
        }
        // --------------------------------------------------------------------------------
        /// <summary>
        /// Function to get the display column id of the table
        /// </summary>
        /// <param name="strConnectionString">Connection string</param>
        /// <param name="strColId">Col Id</param>
        /// <returns>
        /// Col Show clsColumn object
        /// </returns>
        private clsColumn GetColumnShow(string strConnectionString, string strColId)
        {
            // Two lookups: a GetSingleValue on the column with a fixed key, then GetTable on the
            // first returned row's id. The result holds the table row's data and id in the places
            // ReadColumns uses for table name and table id, and the first row's data as the column
            // name. Returns null if either lookup finds nothing.
            MainClass m = new MainClass(strConnectionString);
            Collection<sNorvivexFrameWorkInputs> lstTransferData = new Collection<sNorvivexFrameWorkInputs>();
            lstTransferData.Add(new sNorvivexFrameWorkInputs(eCommandType.GetSingleValue, strColId, "50fb95ae-eacb-48ff-a853-d21134229f2c"));
            List<clsSharedColumnNorvivexFrameWork_CacheRow> lstReturnData = m.MainFunc(lstTransferData, null);
            if (lstReturnData.Count > 0)
            {
                clsSharedColumnNorvivexFrameWork_CacheRow r1 = GetTable(strConnectionString,lstReturnData[0].m_strId);

                if (r1 != null)
                {
                    return new clsColumn(r1.m_strData, r1.m_strId, lstReturnData[0].m_strData, true, null, null);
                }
            }
            return null;
        }
        // --------------------------------------------------------------------------------
        /// <summary>
        /// Function to get the Fk column of the table
        /// </summary>
        /// <param name="strConnectionString">Connection string</param>
        /// <param name="strColId">Col Id</param>
        /// <returns>
        /// Col Fk clsColumn object
        /// </returns>
        private clsColumn GetColumnFk(string strConnectionString, string strColId)
        {
            // Same two-step lookup as GetColumnShow with a different key. CreateQuery uses the
            // result's table name and column name as the target of the inner join.
            MainClass m = new MainClass(strConnectionString);
            Collection<sNorvivexFrameWorkInputs> lstTransferData = new Collection<sNorvivexFrameWorkInputs>();
            lstTransferData.Add(new sNorvivexFrameWorkInputs(eCommandType.GetSingleValue, strColId, "F140AA61-F803-404F-A88F-EFD6FED8E67F"));
            List<clsSharedColumnNorvivexFrameWork_CacheRow> lstReturnData = m.MainFunc(lstTransferData, null);
            if (lstReturnData.Count > 0)
            {
                clsSharedColumnNorvivexFrameWork_CacheRow r1 = GetTable(strConnectionString, lstReturnData[0].m_strId);

                if (r1 != null)
                {
                    return new clsColumn(r1.m_strData, r1.m_strId, lstReturnData[0].m_strData, true, null, null);
                }
            }
            return null;
        }
        // --------------------------------------------------------------------------------
        /// <summary>
        /// Function to get the table name of the table
        /// </summary>
        /// <param name="strConnectionString">Connection string</param>
        /// <param name="strColId">Col Id</param>
        /// <returns>
        /// Row of the table
        /// </returns>
        private clsSharedColumnNorvivexFrameWork_CacheRow GetTable(string strConnectionString, string strColId)
        {
            // Runs a GetRow command on the given id and returns the first row, or null when
            // nothing comes back; callers pass an id found by an earlier lookup rather than a
            // column id.
            MainClass m = new MainClass(strConnectionString);
            Collection<sNorvivexFrameWorkInputs> lstTransferData = new Collection<sNorvivexFrameWorkInputs>();
            lstTransferData.Add(new sNorvivexFrameWorkInputs(eCommandType.GetRow, strColId, "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3"));
            List<clsSharedColumnNorvivexFrameWork_CacheRow> lstReturnData = m.MainFunc(lstTransferData, null);
            if (lstReturnData.Count > 0)
            {
                return lstReturnData[0];
            }
            return null;
        }
        // --------------------------------------------------------------------------------
        /// <summary>
        /// Function to read the columns of the table using Table Id
        /// </summary>
        /// <param name="strConnectionString">Connection string</param>
        /// <param name="strTableTF_Id">Table id in the norvivex framework table</param>
        /// <param name="strTableName">Table name</param>
        /// <returns>List of column</returns>
        private List<clsColumn> ReadColumns(string strConnectionString, string strTableTF_Id, string strTableName)
        {
            // Builds one clsColumn per column row of the table. Each carries the table name, the
            // table id, the column name, the show flag, and the optional FK and display columns
            // found by the helper lookups.
            List<clsColumn> lstCol = new List<clsColumn>();
            string strTbl = strTableName;
            // An empty name is looked up with clsNorvivexFramWork.GetRow; the text it returns
            // through strRes is not checked here.
            if (strTbl == "")
            {
                // GET TABLE NAME
                clsNorvivexFramWork clstf = new clsNorvivexFramWork(strConnectionString);
                string strRes = "";
                clsNorvivexFramWork.clsRow r = clstf.GetRow("TelsaFrameWork", strTableTF_Id, ref strRes);
                strTbl = r.m_strData;
            }
            // COLUMN
            MainClass m = new MainClass(strConnectionString);
            Collection<sNorvivexFrameWorkInputs> lstTransferData = new Collection<sNorvivexFrameWorkInputs>();
            // Each returned row is one column of the table: its id feeds the helper lookups and
            // its data becomes the column name.
            lstTransferData.Add(new sNorvivexFrameWorkInputs(eCommandType.GetSingleValue, strTableTF_Id, "5C49E033-53AE-4A9B-8751-A6709846E2F4"));
            List<clsSharedColumnNorvivexFrameWork_CacheRow> lstReturnData = m.MainFunc(lstTransferData, null);
            foreach (clsSharedColumnNorvivexFrameWork_CacheRow r in lstReturnData)
            {
                // Every column costs three to five MainClass calls. There is one call each for
                // IsColumnShow, GetColumnFk and GetColumnShow, plus one GetTable call for each of
                // the last two when it finds a row. So a ten-column table makes 30 to 50 calls.
                bool bShow = IsColumnShow(strConnectionString, r.m_strId);
                clsColumn colFK = GetColumnFk(strConnectionString, r.m_strId);
                clsColumn colShow = GetColumnShow(strConnectionString, r.m_strId);
                lstCol.Add(new clsColumn(strTbl,strTableTF_Id,r.m_strData,bShow,colFK,colShow));
            }
            return lstCol;
        }
        // --------------------------------------------------------------------------------
        /// <summary>
        /// Function to escape a name used between brackets in a query
        /// </summary>
        /// <param name="strName">Table or column name</param>
        /// <returns>Escaped name</returns>
        private string EscapeName(string strName)
        {
            // Doubles each closing bracket so a name stays one bracketed identifier; for example,
            // a]b becomes a]]b and is written [a]]b]. A null name is returned unchanged.
            return strName == null ? strName : strName.Replace("]", "]]");
        }
        // --------------------------------------------------------------------------------
        /// <summary>
        /// Function to create the select query of the shown columns
        /// </summary>
        /// <param name="listColumn">List of column</param>
        /// <returns>Select query</returns>
        private string CreateQuery(List<clsColumn> listColumn)
        {
            // The first column's table, shown or not, becomes the base table with alias t. A shown
            // column that has both an FK and a display column is replaced by the display column of
            // a joined table; every other shown column is selected from t.
            string strCol = "";
            string strTbl = "";
            List<string> lstTbl = new List<string>();
            for (int i = 0; i < listColumn.Count; i++)
            {
                if (i == 0)
                {
                    strTbl += "[" + EscapeName(listColumn[i].m_strTableName) + "] as t ";
                }
                if (listColumn[i].m_bShow)
                {
                    if (strCol.Length > 0) strCol += ", ";
                    if (listColumn[i].m_ColShow != null && listColumn[i].m_colFK != null)
                    {
                        string strTbl1 = "";
                        // The alias is "t" plus the join's position in lstTbl: the first
                        // distinct join is t0, the next t1.
                        string strKey = listColumn[i].m_colFK.m_strTableName + "|" + listColumn[i].m_strName + "|" + listColumn[i].m_colFK.m_strName;
                        // Searches earlier joins for the same key so a repeated join reuses its
                        // alias.
                        for (int k = 0; k < lstTbl.Count; k++)
                        {
                            if (lstTbl[k] == strKey)
                            {
                                strTbl1 = "t" + k.ToString();
                            }
                        }
                        // No earlier join matched: add the key, take its new index as the alias,
                        // and append the join once.
                        if (strTbl1.Length == 0)
                        {
                            lstTbl.Add(strKey);
                            strTbl1 = "t" + (lstTbl.Count - 1).ToString();
                            strTbl += " inner join [dbo].[" + EscapeName(listColumn[i].m_colFK.m_strTableName) + "] as " + strTbl1 + " on t.[" + EscapeName(listColumn[i].m_strName) + "] = " + strTbl1 + ".[" + EscapeName(listColumn[i].m_colFK.m_strName) + "]";
                        }
                        strCol += strTbl1 + ".[" + EscapeName(listColumn[i].m_ColShow.m_strName) + "] as [" + EscapeName(listColumn[i].m_ColShow.m_strName) + "]";
                    }
                    else
                    {
                        strCol += "t.[" + EscapeName(listColumn[i].m_strName) + "] as [" + EscapeName(listColumn[i].m_strName) + "]";
                    }
                }
            }
            // strTbl starts with the bracketed base table name, so the prefix makes it
            // [dbo].[name] as t followed by any joins.
            return "select " + strCol + " from [dbo]." + strTbl;
        }
        // --------------------------------------------------------------------------------
        public void ExportTFTable(string strConnectionString, string strTableTF_Id, string strExcelDirectory, string strFileNameWithoutExtention, clsLog log = null)
        {
            // Reads the table row (id and name) and its columns, then shows frmSetting modally.
            // Afterwards it either exports the whole table or exports a query over the columns
            // left checked.
            m_LogMng = log;
            clsNorvivexFramWork clstf = new clsNorvivexFramWork(strConnectionString);
            string strRes = "";
            clsNorvivexFramWork.clsRow r = clstf.GetRow("TelsaFrameWork", strTableTF_Id, ref strRes);
            List<clsColumn> lstCol = ReadColumns(strConnectionString,r.m_strID,r.m_strData);
            // The wait window is hidden while the settings dialog is open and shown again after it
            // closes.
            if (m_frmReport != null) m_frmReport.Hide();
            frmSetting frm = new frmSetting(lstCol);
            frm.ShowDialog();
            if (m_frmReport != null) m_frmReport.Show();
            // m_bMainTable stays false unless the user picks the Main Table option.
            if (frm.m_bMainTable)
            {
                ExportCompeleteTable(strConnectionString, r.m_strData, strExcelDirectory, strFileNameWithoutExtention,log);
            }
            else
            { 
                // GetColumnList returns the same list passed to the dialog, with m_bShow updated
                // from its checkboxes when Next was pressed.
                string strQuery = this.CreateQuery(frm.GetColumnList());
                // The query is built before the thread starts; this method returns at once while
                // the export runs on the new thread.
                Thread th = new Thread(() => thJob_ExportQueryOfTableToExcel(strConnectionString, strQuery, strExcelDirectory, strFileNameWithoutExtention));
                th.Start();
            }
        }
        // --------------------------------------------------------------------------------
        public void ExportCompeleteTable(string strConnectionString, string strTableName, string strExcelDirectory, string strFileNameWithoutExtention, clsLog log = null)
        {
            m_LogMng = log;
            string strQuery = "select * from ";
            // A name not starting with a bracket is escaped and bracketed, so Orders becomes
            // [Orders]. A name starting with one is used as given, so [dbo].[Orders] passes
            // through unchanged.
            if (!strTableName.StartsWith("["))
            {
                strQuery += "[" + EscapeName(strTableName) + "]";
            }
            else
            {
                strQuery += strTableName;
            }
            Thread th = new Thread(() => thJob_ExportQueryOfTableToExcel(strConnectionString, strQuery, strExcelDirectory, strFileNameWithoutExtention));
            th.Start();
        }
        // --------------------------------------------------------------------------------
        public void ExportPartOfTable(string strConnectionString, string strQuery, string strExcelDirectory, string strFileNameWithoutExtention, clsLog log = null)
        {
            m_LogMng = log;
            // The query is run exactly as the caller wrote it.
            Thread th = new Thread(() => thJob_ExportQueryOfTableToExcel(strConnectionString, strQuery, strExcelDirectory, strFileNameWithoutExtention));
            th.Start();
        }
        // --------------------------------------------------------------------------------
        public void ExportDataGridView(DataGridView dgv, string strExcelDirectory, string strFileNameWithoutExtention, clsLog log = null)
        {
            m_LogMng = log;
            // The grid object is handed to the new thread, which reads its columns and cells from
            // there.
            Thread th = new Thread(() => thJob_ExportDataGridViewToExcel(dgv, strExcelDirectory, strFileNameWithoutExtention));
            th.Start();
        }
        // --------------------------------------------------------------------------------
        public void ExportDataTable(DataTable dt, string strExcelDirectory, string strFileNameWithoutExtention, clsLog log = null)
        {
            m_LogMng = log;
            Thread th = new Thread(() => thJob_ExportDataTableToExcel(dt, strExcelDirectory, strFileNameWithoutExtention));
            th.Start();
        }
        // --------------------------------------------------------------------------------
        // Method1-exportQueryOfTableToExcel
        // --------------------------------------------------------------------------------
        private void thJob_ExportQueryOfTableToExcel(string strConnectionString, string strQuery, string strExcelDirectory, string strFileNameWithoutExtention)
        {
            // ExportQueryToExcel catches its own exceptions, so StopWaitWindow is reached after a
            // failed export too.
            StartWaitWindow("Export Table");
            ExportQueryToExcel(strConnectionString, strQuery, strExcelDirectory, strFileNameWithoutExtention);
            StopWaitWindow();
        }
        // --------------------------------------------------------------------------------
        // Method2-ExportDataGridViewToExcel
        // --------------------------------------------------------------------------------
        private void thJob_ExportDataGridViewToExcel(DataGridView dgv, string strExcelDirectory, string strFileNameWithoutExtention)
        {
            // Adds a backslash only when missing and appends .csv; for example, dir and report
            // give dir\report.csv, and dir\ gives the same path.
            string strPath = strExcelDirectory;
            strPath += strExcelDirectory.EndsWith("\\") ? "" : "\\";
            strPath += strFileNameWithoutExtention + ".csv";
            StartWaitWindow("Export DataGridView");
            ExportDataGridViewToExcel(dgv, strPath);
            StopWaitWindow();
        }
        // --------------------------------------------------------------------------------
        // Method3-ExportDataTableToExcel
        // --------------------------------------------------------------------------------
        private void thJob_ExportDataTableToExcel(DataTable dt, string strExcelDirectory, string strFileNameWithoutExtention)
        {
            string strPath = strExcelDirectory;
            strPath += strExcelDirectory.EndsWith("\\") ? "" : "\\";
            strPath += strFileNameWithoutExtention + ".csv";
            StartWaitWindow("Export DataTable");
            ExportDataTableToExcel(dt, strPath);
            StopWaitWindow();
        }
        // --------------------------------------------------------------------------------
        /// <summary>
        /// Private sub procedure to export the query done from the table. 
        /// </summary>
        /// <param name="strConnectionString">
        /// Connection String 
        /// </param>
        /// <param name="strQuery">Query</param>
        /// <param name="strExcelDirectory">Excel path</param>
        /// <param name="strFileNameWithoutExtention">Excel file name</param>
        /// <returns></returns>
        private void ExportQueryToExcel(string strConnectionString, string strQuery, string strExcelDirectory, string strFileNameWithoutExtention)
        {
            try
            {
                string strError = "";
                DataTable dt = new DataTable();
                // FillDataTable reports success through its return value and puts the error text
                // in strError.
                if (clsGeneralTools.FillDataTable(strConnectionString, strQuery, ref dt, ref strError, ""))
                {
                    string strPath = strExcelDirectory;
                    strPath += strExcelDirectory.EndsWith("\\") ? "" : "\\";
                    strPath += strFileNameWithoutExtention + ".csv";
                    // The CSV path is built the same way as in the other thread jobs.
                    ExportDataTableToExcel(dt, strPath); 
                }
                else
                {
                    // A failed fill is both written to m_LogMng, when set, and raised to the wait
                    // window.
                    if (m_LogMng != null) m_LogMng.AddExceptionLog(strError, 1, 3);
                    RaisedLog(eLogType.Error, strError);
                }
            }
            catch(Exception ex)
            {
                // Exceptions from filling or building the path are reported the same way as a
                // failed fill.
                if (m_LogMng != null) m_LogMng.AddExceptionLog(ex.Message, 1, 3);
                RaisedLog(eLogType.Error, ex.Message);
            }
        }
        // --------------------------------------------------------------------------------
        /// <summary>
        /// Private sub procedure to export the datatable to excel by csv. 
        /// </summary>
        /// <param name="dt">
        /// Datatable
        /// </param>
        /// <param name="strExcelFilePath">Excel path</param>
        /// <returns></returns>
        private void ExportDataTableToExcel(DataTable dt, string strExcelFilePath)
        {
            // Writes a header line and then one line per row, with every field in double quotes.
            try
            {
                var lines = new List<string>();

                string[] columnNames = dt.Columns.Cast<DataColumn>().
                                                  Select(column => column.ColumnName).
                                                  ToArray();

                // Header names are wrapped in double quotes without further change.
                var header = string.Join(",", columnNames.Select(name => $"\"{name}\""));
                lines.Add(header);

                // Values are converted to text with any double quote doubled. A DBNull value
                // becomes "" and a row of 1 and abc becomes "1","abc".
                var valueLines = dt.AsEnumerable()
                                   .Select(row => string.Join(",", row.ItemArray.Select(val => "\"" + Convert.ToString(val).Replace("\"", "\"\"") + "\"")));

                lines.AddRange(valueLines);
                // Encoding.UTF8 writes a byte order mark, and any existing file at the path is
                // replaced.
                File.WriteAllLines(strExcelFilePath, lines,Encoding.UTF8);
            }
            catch (Exception ex)
            {
                // The log entry carries the file path after the message; the wait window gets the
                // message alone.
                if (m_LogMng != null) m_LogMng.AddExceptionLog(ex.Message + " : " + strExcelFilePath, 1, 3);
                RaisedLog(eLogType.Error, ex.Message);
            }
        }
        // --------------------------------------------------------------------------------
        /// <summary>
        /// Private sub procedure to export the datagridview to excel file by csv. 
        /// </summary>
        /// <param name="dgv">
        /// Datagridview
        /// </param>
        /// <param name="strExcelFilePath">Excel path</param>
        /// <returns></returns>
        private void ExportDataGridViewToExcel(DataGridView dgv, string strExcelFilePath)
        {
            // Writes the header from each column's Name in upper case. Every field, the last
            // included, is followed by a comma, so two columns a and b give the header line A,B,
            // and each row line also ends in a comma.
            try
            {
                int iColCount;
                StreamWriter sw;
                // false means an existing file is overwritten rather than appended to.
                sw = new StreamWriter(strExcelFilePath, false, Encoding.UTF8);
                // First we will write the headers.
                iColCount = dgv.Columns.Count;
                for (int i = 0; i < iColCount; i++)
                {
                    sw.Write(dgv.Columns[i].Name.ToString().ToUpper() + ",");
                }
                sw.WriteLine();
                // Now write all the rows.
                for (int i = 0; i < dgv.Rows.Count; i++)
                {
                    for (int j = 0; j < iColCount; j++)
                    {

                        // The pauses add at least 1 ms per cell and 10 ms per row; for example,
                        // 100 rows of 5 columns take at least 100 × (5 + 10) = 1500 ms.
                        Thread.Sleep(1);
                        // Null values and image cells are written as empty fields. A value with a
                        // comma, double quote or line break is written in double quotes.
                        if (dgv.Rows[i].Cells[j].Value != null && !(dgv.Rows[i].Cells[j] is DataGridViewImageCell))
                        {

                            string strValue = Convert.ToString(dgv.Rows[i].Cells[j].Value);
                            // Unlike the DataTable export, a value is quoted only when it contains
                            // a comma, quote or line break, and its inner quotes are doubled; for
                            // example, a"b becomes "a""b".
                            if (strValue.IndexOfAny(new[] { ',', '"', '\r', '\n' }) >= 0)
                                strValue = "\"" + strValue.Replace("\"", "\"\"") + "\"";
                            sw.Write(strValue + ",");

                        }
                        else
                        {
                            sw.Write(",");
                        }
                    }
                    Thread.Sleep(10);
                    sw.WriteLine();
                }
                // Closing flushes the buffered writer so the file holds all rows.
                sw.Close();
            }
            catch (Exception ex)
            {
                if (m_LogMng != null) m_LogMng.AddExceptionLog(ex.Message + " : " + strExcelFilePath, 1, 3);
                RaisedLog(eLogType.Error, ex.Message);
            }
        }
        // --------------------------------------------------------------------------------
    }
}
