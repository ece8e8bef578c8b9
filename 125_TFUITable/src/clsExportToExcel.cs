/*
 * Exports a range of DataTable rows into a new Excel workbook through COM interop on a background
 * thread, and reports progress in a wait-and-report window. The constructor wires the private log
 * event to a handler that adds Success or Error lines to that window, then shows the window.
 * ExportDataTable returns at once. Its thread brackets the job with Start and Finish on the
 * window. The job writes one header row of user-visible column names and one worksheet row per
 * exported data row, saves the workbook as .xlsx, and releases the COM objects. The finalizer asks
 * the window to close through BeginInvoke.
 */
using Microsoft.Office.Interop.Excel;
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Threading;
using System.Windows.Forms;
using TFUITools;

namespace TFUITable
{
    public class clsExportToExcel
    {
        private delegate void m_delLogHandler(string strLog, bool bSuccess);
        /// <summary>
        /// Raised by SetLogEvent. The constructor subscribes clsExportToExcel_m_eventLog, which
        /// turns each entry into a window line.
        /// </summary>
        private event m_delLogHandler m_eventLog;
        private frmWaitAndReport m_frmWait;

        private void SetLogEvent(string strLog, bool bSuccess)
        {
            // The handler is copied into a local first, so that an unsubscribe between the null
            // check and the call cannot lead to a call on null.
            m_delLogHandler del = m_eventLog;
            if (del != null) del(strLog, bSuccess);

        }
        public clsExportToExcel()
        {
            m_eventLog += clsExportToExcel_m_eventLog;
            m_frmWait = new TFUITools.frmWaitAndReport();
            m_frmWait.Show();
        }
        /// <summary>
        /// The finalizer runs on the garbage collector's finalizer thread, so it cannot close the
        /// form directly. It posts Close to the form's own thread, and only does so when the form
        /// still has a live handle.
        /// </summary>
        ~clsExportToExcel()
        {
            frmWaitAndReport frm = m_frmWait;
            if (frm != null && !frm.IsDisposed && frm.IsHandleCreated)
            {
                try
                {
                    frm.BeginInvoke(new MethodInvoker(frm.Close));
                }
                catch (InvalidOperationException)
                {
                    // The window was closed in the meantime.
                }
            }
        }
        /// <summary>
        /// Decrements the COM wrapper's reference count for obj. On failure it logs an error and
        /// returns false. GC.Collect runs on both paths.
        /// </summary>
        private bool ReleaseObject(object obj)
        {
            try
            {
                Marshal.ReleaseComObject(obj);
                obj = null;
            }
            catch (Exception ex)
            {
                obj = null;
                SetLogEvent("Unable to release the object " + ex.Message, false);
                return false;
            }
            finally
            {
                GC.Collect();
            }

            return true;
        }

        /// <summary>
        /// Only starts the worker thread and returns. The export result is never passed back to the
        /// caller, and listColumn and dt are read from that thread while it runs.
        /// </summary>
        public void ExportDataTable(List<clsColumn> listColumn, System.Data.DataTable dt, string strExcelPath, int iStartIndex, int iCount)
        {
            Thread thread = new Thread(() => th_ExportDataTable(listColumn, dt, strExcelPath, iStartIndex, iCount));
            thread.Start();

        }
        private void th_ExportDataTable(List<clsColumn> listColumn, System.Data.DataTable dt, string strExcelPath, int iStartIndex, int iCount)
        {
            m_frmWait.Start("Create Horizontal Table in TF");//對話框開始runnning，UI不能BLOCK
            thJob_ExportDataTable(listColumn, dt, strExcelPath, iStartIndex, iCount);
            m_frmWait.Finish();//對話框開始finish，UI不BLOCK
        }
        private bool thJob_ExportDataTable(List<clsColumn> listColumn, System.Data.DataTable dt, string strExcelPath, int iStartIndex, int iCount)
        {
            // Constructing Application starts an Excel instance. Every path below closes it and
            // releases the COM objects, so that the instance does not stay running.
            Microsoft.Office.Interop.Excel.Application excelApp = new Microsoft.Office.Interop.Excel.Application();
            Microsoft.Office.Interop.Excel.Workbook excelWorkbook = null;
            Microsoft.Office.Interop.Excel.Worksheet excelWorkSheet = null;

            if (excelApp == null)
            {
                SetLogEvent("Excel app is not instlled", false);
                return false;
            }

            try
            {
                excelApp.Visible = false;
                excelWorkbook = excelApp.Workbooks.Add();
                // Sheets is indexed from 1, so this is the first sheet of the new workbook.
                excelWorkSheet = excelWorkbook.Sheets[1];
                Microsoft.Office.Interop.Excel.Range range = excelWorkSheet.UsedRange;
                SetLogEvent("Rows count : " + iCount.ToString(), true);
                // Cells takes [row, column], so iRowCount moves across worksheet columns here.
                // Header names fill row 1 from column 1, and columns with m_bShowInTableByUser
                // false take no space.
                int iRowCount = 1;
                for (int i = 0; i < listColumn.Count; i++)
                {
                    if (listColumn[i].m_bShowInTableByUser)
                    {
                        range.Cells[1, iRowCount] = listColumn[i].m_strName;
                        // A one-cell range around the header just written, used to give it a green
                        // background and white text.
                        var myRange = excelWorkSheet.Range[excelWorkSheet.Cells[1, iRowCount], excelWorkSheet.Cells[1, iRowCount]];
                        myRange.Interior.Color = System.Drawing.Color.Green;
                        myRange.Font.Color = System.Drawing.Color.White;
                        iRowCount++;
                    }
                }
                // iColCount is the worksheet row, starting at 2 below the header. For example,
                // iStartIndex 10 and iCount 3 put DataTable rows 10, 11 and 12 on worksheet rows
                // 2, 3 and 4.
                int iColCount = 2;
                for (int i = iStartIndex; i < iStartIndex + iCount; i++)
                {
                    iRowCount = 1;
                    for (int j = 0; j < listColumn.Count; j++)
                    {
                        if (listColumn[j].m_bShowInTableByUser)
                        {
                            // DBNull becomes an empty string. Each visible column's m_strName must
                            // exist in dt, and i must be below dt.Rows.Count; otherwise the
                            // indexer throws and the catch block ends the export.
                            var val = dt.Rows[i][listColumn[j].m_strName] == DBNull.Value ? "" : dt.Rows[i][listColumn[j].m_strName].ToString();
                            range.Cells[iColCount, iRowCount] = val;

                            iRowCount++;

                        }

                    }
                    iColCount++;
                    // Logs i + 1, the 1-based position of the row in dt.
                    SetLogEvent("Export Row " + (i + 1).ToString(), true);
                }
                // xlOpenXMLWorkbook saves in .xlsx format. If the path is invalid or cannot be
                // written, SaveAs throws and the catch path closes Excel.
                excelWorkbook.SaveAs(strExcelPath, Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook);
                SetLogEvent("Save excel file in " + strExcelPath, true);

                bool bSuccess = true;
                // The worksheet is released before the workbook is closed and Excel quits. The
                // workbook and the application are released after that. Any release failure is
                // logged inside ReleaseObject.
                bSuccess &= ReleaseObject(excelWorkSheet);
                excelWorkbook.Close(true);
                excelApp.Application.Quit();
                bSuccess &= ReleaseObject(excelWorkbook);
                bSuccess &= ReleaseObject(excelApp);
                return true;
            }
            catch (Exception ex)
            {

                // On any failure, the code logs the message and tries to close the workbook
                // without saving and quit Excel. It then releases whichever COM objects were
                // created, so that no Excel process stays behind.
                SetLogEvent("Exception : " + ex.Message, false);
                try
                {
                    if (excelWorkbook != null) excelWorkbook.Close(false);
                    excelApp.Quit();
                }
                catch (Exception exClose)
                {
                    SetLogEvent("Unable to close Excel " + exClose.Message, false);
                }
                if (excelWorkSheet != null) ReleaseObject(excelWorkSheet);
                if (excelWorkbook != null) ReleaseObject(excelWorkbook);
                ReleaseObject(excelApp);
                return false;
            }
        }
        /// <summary>
        /// Maps bSuccess to a Success or an Error line in the wait window. The handler is called
        /// from the export thread.
        /// </summary>
        private void clsExportToExcel_m_eventLog(string strLog, bool bSuccess)
        {
            if (bSuccess)
            {
                m_frmWait.AddItemToListView(frmWaitAndReport.eReport.Success, strLog);
            }
            else
            {
                m_frmWait.AddItemToListView(frmWaitAndReport.eReport.Error, strLog);
            }
        }
    }
}
